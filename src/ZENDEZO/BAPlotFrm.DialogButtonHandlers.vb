' Handles the plot options dialog's buttons and menus. OK saves the serialized _plot options into
' _plotInType.InString and clears _plotFlag before closing. Cancel sets _plotFlag and closes
' without saving, so the caller can tell the two outcomes apart once the form has closed. The help
' items open topics whose identifiers are read from the string table. The split-button handlers
' route a chosen line style to the matching line object in _plot, keep paired grid axes in step,
' and then start a background render.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class BAPlotFrm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Serializing just before Close captures the options as they stand when OK is pressed. Cancel
	''' skips this step, so InString keeps its earlier value.
	''' </summary>
	Private Sub OnOkClicked(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Btn_OK.Click, Menu_File_OK.Click
		_plotFlag = False
		_plotInType.InString = _plot.Serialize() ' Save the Options

		Me.Close()
	End Sub

    Private Sub OnCancelClicked(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Btn_Cancel.Click, Menu_File_Cancel.Click
        _plotFlag = True

        Me.Close()
    End Sub
    Private Sub OnHelpOneClicked(eventSender As Object, eventArgs As EventArgs) Handles Menu_Help_Plot.Click
        Dim Info As String = StringTable.ReadString(55205)
        HelpLauncher.OpenHelpTopic(Info, 0)
    End Sub
    Private Sub OnHelpTwoClicked(eventSender As Object, eventArgs As EventArgs) Handles Menu_Help_CommonComponents.Click
        Dim Info As String = StringTable.ReadString(55222)
        HelpLauncher.OpenHelpTopic(Info, 0)
    End Sub
    ''' <summary>
    ''' This method has no Handles clause, so it runs only once it is attached with AddHandler.
    ''' DirectCast throws an InvalidCastException if the sender is not a SplitButton.
    ''' </summary>
    Private Sub OnSplitButtonReset(eventSender As Object, eventArgs As EventArgs)
        Dim poo As RenlevoControls.SplitButton = DirectCast(eventSender, RenlevoControls.SplitButton)
        PlotRenderer3.ConfigureSplitButton(poo)
    End Sub

    Private Sub OnSplitButtonSelected(sender As Object, e As EventArgs)
        Dim SB As RenlevoControls.SplitButton = sender
        ' SelectedIndex is zero-based, so the first entry in the list is passed on as style 1.
        Dim t1 As Integer = SB.SelectedIndex + 1
        Dim n1 As String = SB.Name

        ' The match is on the control's Name, not on the instance, so two split buttons sharing a
        ' Name would both take the first matching Case.
        Select Case n1
            Case bPlotSplit.Name
                PlotRenderer3.DrawLinePreview(t1, bPlotSplit, _plot.PD.BackgroundFrame)
            Case lSplit.Name
                PlotRenderer3.DrawLinePreview(t1, lSplit, _plot.Line45.Line)
            Case lSplitX.Name
                PlotRenderer3.DrawLinePreview(t1, lSplitX, _plot.Axis(0).Line)
            Case lSplitY.Name
                PlotRenderer3.DrawLinePreview(t1, lSplitY, _plot.Axis(1).Line)
            Case lSplitD.Name
                PlotRenderer3.DrawLinePreview(t1, lSplitD, _plot.Axis(2).Line)
            Case lSplitA.Name
                PlotRenderer3.DrawLinePreview(t1, lSplitA, _plot.Axis(3).Line)
            Case lSplitT.Name
                PlotRenderer3.DrawLinePreview(t1, lSplitT, _plot.Legend.Frame)
            ' After the preview call on Axis(0), a Clone of its major grid line is assigned to
            ' Axis(1) so both axes carry the same style. The minor-grid case and the
            ' Axis(3)-to-Axis(2) cases follow the same pattern.
            Case lymajorSplitX.Name
                PlotRenderer3.DrawLinePreview(t1, lymajorSplitX, _plot.Axis(0).GridMajor.Line)

                'apply change to whole
                _plot.Axis(1).GridMajor.Line = _plot.Axis(0).GridMajor.Line.Clone() 'both axes same
            Case lyMinorSplit.Name
                PlotRenderer3.DrawLinePreview(t1, lyMinorSplit, _plot.Axis(0).GridMinor.Line)
                'apply change to whole
                _plot.Axis(1).GridMinor.Line = _plot.Axis(0).GridMinor.Line.Clone() 'both axes same
            Case lDsplitma.Name
                PlotRenderer3.DrawLinePreview(t1, lDsplitma, _plot.Axis(3).GridMajor.Line)
                'apply change to whole
                _plot.Axis(2).GridMajor.Line = _plot.Axis(3).GridMajor.Line.Clone()
            Case lDSplitMi.Name
                PlotRenderer3.DrawLinePreview(t1, lDSplitMi, _plot.Axis(3).GridMinor.Line)
                'apply change to whole
                _plot.Axis(2).GridMinor.Line = _plot.Axis(3).GridMinor.Line.Clone()
            Case lBMSplit.Name
                PlotRenderer3.DrawLinePreview(t1, lBMSplit, _plot.GridLine1(1).Line)
            Case lEMSplit.Name
                PlotRenderer3.DrawLinePreview(t1, lEMSplit, _plot.GridLine2(1).Line)
            Case lBMdSplit.Name
                PlotRenderer3.DrawLinePreview(t1, lBMdSplit, _plot.GridLine1(0).Line)
            Case lEMdSplit.Name
                PlotRenderer3.DrawLinePreview(t1, lEMdSplit, _plot.GridLine2(0).Line)
            Case cFLSplit.Name
                ' The index from LineAnylvl is shifted by one, so its item 0 selects
                ' _plot.Line(1).
                PlotRenderer3.DrawLinePreview(t1, cFLSplit, _plot.Line(LineAnylvl.SelectedIndex + 1).Line)
            Case sunsplt.Name
                PlotRenderer3.DrawLinePreview(t1, sunsplt, _plot.Sun.Line)
        End Select
        ' The render starts after every selection, including one whose name matches no Case.
        StartBackgroundRender()

    End Sub


End Class
End Namespace
