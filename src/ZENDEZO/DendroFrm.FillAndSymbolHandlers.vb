' Event handlers for a dendrogram form's split buttons, which edit line styles, fills and plot
' symbols of the shared _dendro object. Each handler casts the sender to a SplitButton and
' compares its Name with the form's buttons to pick which part of _dendro to edit. The line, fill
' and symbol-name handlers record a numeric code in _ghostAction, and the symbol-name handler also
' sets _dendroCount1, before opening an AxisHelper or PlotRenderer3 editor. The handlers that
' change the chart's settings end by calling RunAnalysis, while the plain click handlers only
' prepare the button's own menu or images. The picture checkbox handler acts only once
' _isInitialized is set.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class DendroFrm
	Inherits System.Windows.Forms.Form
#Region "Global Form Variables"

	''*************************************************************
	''    HeightsLine1
	Private Sub LineButton_Click(ByVal sender As Object, ByVal e As System.EventArgs)
		' ColorName holds the editor title read from StringTable and stays Nothing when no branch
		' matches.
		Dim ColorName As String = Nothing
		Dim Btn As RenlevoControls.SplitButton = DirectCast(sender, RenlevoControls.SplitButton)
		Dim Index As Integer
		Dim btnName As String = Btn.Name
		' Buttons are matched by Name, not by reference; an unmatched sender opens no dialog and
		' leaves _ghostAction as it was, yet RunAnalysis still runs at the end.
		If btnName = Me.SplitButton01.Name Then
			' Each branch stores its own code in _ghostAction: 301 to 312 for axis, grid and
			' outline lines, then 329, 319, 320 and 558.
			_ghostAction = 301
			ColorName = StringTable.ReadString(55254)
			AxisHelper.ShowLineStyleDialog(ColorName, Me.SplitButton01, _dendro.Axis(0).Line, _dendro.Axis(0).LineAddEnds, FormType)
		ElseIf btnName = Me.SplitButton10.Name Then
			_ghostAction = 302
			ColorName = StringTable.ReadString(55297)
			AxisHelper.ShowLineStyleDialog(ColorName, Me.SplitButton10, _dendro.Axis(1).Line, _dendro.Axis(1).LineAddEnds, FormType)
		ElseIf btnName = Me.SplitButton11.Name Then
			_ghostAction = 303
			ColorName = StringTable.ReadString(55342)
			AxisHelper.ShowLineStyleDialog(ColorName, Me.SplitButton11, _dendro.Axis(2).Line, _dendro.Axis(2).LineAddEnds, FormType)
		ElseIf btnName = Me.SplitButton02.Name Then
			_ghostAction = 304
			ColorName = StringTable.ReadString(55383)
			AxisHelper.ShowLineStyleDialog(ColorName, Me.SplitButton02, _dendro.Axis(3).Line, _dendro.Axis(3).LineAddEnds, FormType)
			''    GridLinesMajor1
		ElseIf btnName = Me.SplitButton06.Name Then
			_ghostAction = 305
			ColorName = StringTable.ReadString(88771)
			AxisHelper.ShowLineStyleDialog(ColorName, Me.SplitButton06, _dendro.Axis(0).GridMajor.Line, _dendro.Axis(0).GridMajor.LineAddEnds, FormType)
			' The dialog edits axis 0's major grid line, and axis 1 then receives a Clone of it,
			' so both axes end up with the same major grid style.
			_dendro.Axis(1).GridMajor.Line = CType(_dendro.Axis(0).GridMajor.Line.Clone(), LegendStructures.LineGroupsStructure)
			''    GridLinesMinor1
		ElseIf btnName = Me.SplitButton05.Name Then
			_ghostAction = 306
			ColorName = StringTable.ReadString(88852)
			AxisHelper.ShowLineStyleDialog(ColorName, Me.SplitButton05, _dendro.Axis(0).GridMinor.Line, _dendro.Axis(0).GridMinor.LineAddEnds, FormType)
			' Minor grid lines follow the same rule: axis 0 is edited and axis 1 takes its Clone.
			_dendro.Axis(1).GridMinor.Line = CType(_dendro.Axis(0).GridMinor.Line.Clone(), LegendStructures.LineGroupsStructure)
			''    GridLinesMajor2
		ElseIf btnName = Me.SplitButton09.Name Then
			_ghostAction = 307
			ColorName = StringTable.ReadString(88933)
			AxisHelper.ShowLineStyleDialog(ColorName, Me.SplitButton09, _dendro.Axis(3).GridMajor.Line, _dendro.Axis(3).GridMajor.LineAddEnds, FormType)
			' In this second pair the direction is reversed: axis 3 is edited and axis 2 takes the
			' Clone.
			_dendro.Axis(2).GridMajor.Line = CType(_dendro.Axis(3).GridMajor.Line.Clone(), LegendStructures.LineGroupsStructure)
			''    GridLinesMinor2
		ElseIf btnName = Me.OptionsSplitButton.Name Then
			_ghostAction = 308
			ColorName = StringTable.ReadString(88990)
			AxisHelper.ShowLineStyleDialog(ColorName, Me.OptionsSplitButton, _dendro.Axis(3).GridMinor.Line, _dendro.Axis(3).GridMinor.LineAddEnds, FormType)
			' Axis 3's minor grid line is copied to axis 2 in the same way.
			_dendro.Axis(2).GridMinor.Line = CType(_dendro.Axis(3).GridMinor.Line.Clone(), LegendStructures.LineGroupsStructure)
			''    GraphOutline2
		ElseIf btnName = Me.SplitButton04.Name Then
			_ghostAction = 309
			ColorName = StringTable.ReadString(89132)
			AxisHelper.ShowLineStyleDialog(ColorName, Me.SplitButton04, _dendro.GridLine1(1).Line, _dendro.GridLine1(1).LineAddEnds, FormType)
			''    GraphOutline2B
		ElseIf btnName = Me.SplitButton03.Name Then
			_ghostAction = 310
			ColorName = StringTable.ReadString(89211)
			AxisHelper.ShowLineStyleDialog(ColorName, Me.SplitButton03, _dendro.GridLine2(1).Line, _dendro.GridLine2(1).LineAddEnds, FormType)
			''    GraphOutline1
		ElseIf btnName = Me.SplitButton08.Name Then
			_ghostAction = 311
			ColorName = StringTable.ReadString(89132)
			AxisHelper.ShowLineStyleDialog(ColorName, Me.SplitButton08, _dendro.GridLine1(0).Line, _dendro.GridLine1(0).LineAddEnds, FormType)
			''    GraphOutline1B
		ElseIf btnName = Me.SplitButton07.Name Then
			_ghostAction = 312
			ColorName = StringTable.ReadString(89290)
			AxisHelper.ShowLineStyleDialog(ColorName, Me.SplitButton07, _dendro.GridLine2(0).Line, _dendro.GridLine2(0).LineAddEnds, FormType)
			''    Outside
		ElseIf btnName = Me.OutsideLine.Name Then
			_ghostAction = 329
			ColorName = StringTable.ReadString(55907)
			' The Outside button edits the plot's background frame, not an axis.
			AxisHelper.ShowLineStyleDialog(ColorName, Me.OutsideLine, _dendro.PlotData.BackgroundFrame, _dendro.PlotData.BackgroundFrameAddEnds, FormType)
			''    InsideMapFrame
		ElseIf btnName = Me.PrimarySplitButton.Name Then
			_ghostAction = 319
			ColorName = StringTable.ReadString(55964)
			AxisHelper.ShowLineStyleDialog(ColorName, Me.PrimarySplitButton, _dendro.Legend.Frame, _dendro.Legend.FrameAddEnds, FormType)
			''   Plot Symbols
		ElseIf btnName = Me.SplitButtonA.Name Then
			' Index is one-based: a selected item at position 2 gives Index 3 and edits Line(3).
			' With nothing selected, SelectedIndex is -1 and Index becomes 0.
			Index = Me.CheckedListFourth.SelectedIndex + 1
			_ghostAction = 320
			' The title is built as two strings around the number, for example first string, then
			' "3", then second string when Index is 3.
			ColorName = StringTable.ReadString(56013) + Index.ToString() + StringTable.ReadString(55239)
			AxisHelper.ShowLineStyleDialog(ColorName, Me.SplitButtonA, _dendro.Line(Index).Line, _dendro.Line(Index).LineAddEnds, FormType)
			''   Legend
		ElseIf btnName = Me.SplitAction.Name Then
			_ghostAction = 558
			ColorName = StringTable.ReadString(163388)
			AxisHelper.ShowLineStyleDialog(ColorName, Me.SplitAction, _dendro.Dendro.NonClusterLine, _dendro.Dendro.NonClusterLineAddEnds, FormType)
		End If
		' RunAnalysis runs after every branch, including the case where no button matched.
		RunAnalysis()
	End Sub
	''*************************************************************
	''
	''*************************************************************
	''    HeightsLine1
	Private Sub OnFillResetClick(ByVal sender As Object, ByVal e As System.EventArgs)
		' ButtonIndex is always 0, so every sender is configured with the same variant.
		Dim ButtonIndex As Integer = 0
		Dim Btn As RenlevoControls.SplitButton = DirectCast(sender, RenlevoControls.SplitButton)
		PlotRenderer3.ConfigureSplitButtonVariant(ButtonIndex, Btn)
	End Sub
	''*************************************************************
	''
	''*************************************************************
	''    Applied To
	Private Sub OnFillColorChanged(ByVal sender As Object, ByVal e As System.EventArgs)
		Dim Btn As RenlevoControls.SplitButton = DirectCast(sender, RenlevoControls.SplitButton)
		' Index is the one-based menu choice. It is passed together with the constant 1 and the
		' target fill to UpdateSplitButtonImage.
		Dim Index As Integer = Btn.SelectedIndex + 1
		Dim BtnName As String = Btn.Name
		' Four buttons map to NonClusterFill, BackgroundFill, InteriorFill and Legend.Fill. Unlike
		' OnFillColorClick, this handler sets no _ghostAction.
		If BtnName = Me.PrintSplitButton.Name Then
			PlotRenderer3.UpdateSplitButtonImage(1, Index, Me.PrintSplitButton, _dendro.Dendro.NonClusterFill)
		ElseIf BtnName = Me.SplitButton2.Name Then
			PlotRenderer3.UpdateSplitButtonImage(1, Index, Me.SplitButton2, _dendro.PlotData.BackgroundFill)
		ElseIf BtnName = Me.SplitButton12.Name Then
			PlotRenderer3.UpdateSplitButtonImage(1, Index, Me.SplitButton12, _dendro.PlotData.InteriorFill)
		ElseIf BtnName = Me.SecondarySplitButton.Name Then
			PlotRenderer3.UpdateSplitButtonImage(1, Index, Me.SecondarySplitButton, _dendro.Legend.Fill)
		End If
		RunAnalysis()
	End Sub
	''*************************************************************
	''
	''*************************************************************
	''    Applied To
	Private Sub OnFillColorClick(ByVal sender As Object, ByVal e As System.EventArgs)
		Dim Btn As RenlevoControls.SplitButton
		Btn = DirectCast(sender, RenlevoControls.SplitButton)
		Dim BtnName As String = Btn.Name
		If BtnName = Me.SplitButton2.Name Then
			' The fill codes are 44, 45, 43 and 559, and each is set before its EditFill call.
			_ghostAction = 44
			PlotRenderer3.EditFill(Me.SplitButton2, _dendro.PlotData.BackgroundFill, FormType)
		ElseIf BtnName = Me.SplitButton12.Name Then
			_ghostAction = 45
			PlotRenderer3.EditFill(Me.SplitButton12, _dendro.PlotData.InteriorFill, FormType)
		ElseIf BtnName = Me.SecondarySplitButton.Name Then
			_ghostAction = 43
			PlotRenderer3.EditFill(Me.SecondarySplitButton, _dendro.Legend.Fill, FormType)
		ElseIf BtnName = Me.PrintSplitButton.Name Then
			_ghostAction = 559
			PlotRenderer3.EditFill(Me.PrintSplitButton, _dendro.Dendro.NonClusterFill, FormType)
		End If
		RunAnalysis()
	End Sub
	''*************************************************************
	''
	''*************************************************************
	''    Applied To
	Private Sub OnSeriesButtonClick(ByVal sender As Object, ByVal e As System.EventArgs)
		Dim Btn As RenlevoControls.SplitButton = DirectCast(sender, RenlevoControls.SplitButton)
		' This only fills the button's image list and does not call RunAnalysis.
		PlotRenderer3.PopulateSplitButtonImages(Btn)
	End Sub
	''*************************************************************
	''
	''*************************************************************
	''    Applied to Plot Symbols section
	Private Sub OnSymbolImageChanged(ByVal sender As Object, ByVal e As System.EventArgs)
		Dim Btn As RenlevoControls.SplitButton = DirectCast(sender, RenlevoControls.SplitButton)
		Dim Index As Integer = Btn.SelectedIndex + 1
		Dim ValueTag As Integer
		Dim BtnName As String = Btn.Name
		' Only SplitButton1 is handled here; any other sender changes nothing but still reaches
		' RunAnalysis.
		If BtnName = Me.SplitButton1.Name Then
			' ValueTag is the one-based group chosen in CheckedListFifth, while Index is the
			' one-based symbol choice from the button's own menu.
			ValueTag = Me.CheckedListFifth.SelectedIndex + 1
			AxisHelper.LoadSymbolStructureByIndex(Index, _dendro.ExtraSymbols.Group(ValueTag))
			' The button image is redrawn from the updated group, so it matches the symbol that
			' was just loaded.
			PlotFormFactory.DrawSymbolImage(3, _dendro.ExtraSymbols.Group(ValueTag), Me.SplitButton1.Image)
		End If
		RunAnalysis()
	End Sub
	''*************************************************************
	''
	''*************************************************************
	''    Applied to Plot Symbols section
	Private Sub OnSymbolNameChanged(ByVal sender As Object, ByVal e As System.EventArgs)
		Dim Index, PlotType As Integer
		Dim ColorName As String
		Dim Btn As RenlevoControls.SplitButton
		Btn = DirectCast(sender, RenlevoControls.SplitButton)
		Dim BtnName As String = Btn.Name
		If BtnName = Me.SplitButton1.Name Then
			' The group is chosen the same one-based way as in OnSymbolImageChanged, for example
			' the second item gives group 2.
			Index = Me.CheckedListFifth.SelectedIndex + 1
			_ghostAction = 46
			' _dendroCount1 keeps the group number that was edited, alongside _ghostAction 46.
			_dendroCount1 = Index
			PlotRenderer3.EditSymbol(_dendro.ExtraSymbols.Group(Index), StringTable.ReadString(56079) + Index.ToString(), FormType)
			PlotFormFactory.DrawSymbolImage(3, _dendro.ExtraSymbols.Group(Index), Me.SplitButton1.Image)
		Else
			''  Based on each group
			SeriesModule.SplitTrailingInteger(Btn.Name, ColorName, PlotType)
			If PlotType = 0 Then
				ColorName = StringTable.ReadString(89365)
			Else
				ColorName = StringTable.ReadString(89408) + PlotType.ToString()
			End If
			_ghostAction = 47
			' In this branch _dendroCount1 takes PlotType instead of a list index.
			_dendroCount1 = PlotType
		End If
		RunAnalysis()
	End Sub
	''*************************************************************
	''
	''*************************************************************
	''    Applied To
	Private Sub OnSymbolButtonClick(ByVal sender As Object, ByVal e As System.EventArgs)
		Dim Btn As RenlevoControls.SplitButton = DirectCast(sender, RenlevoControls.SplitButton)
		' Like OnSeriesButtonClick, this only prepares the button and does not call RunAnalysis.
		PlotRenderer3.LoadExtendedButtons(Btn)
	End Sub

	''' <summary>
	''' Unlike the other handlers here, this one is wired through a Handles clause on tbLegend.
	''' </summary>
	Private Sub OnPictureCheckChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbLegend.CheckedChanged
		' Checkbox changes made before _isInitialized is set are ignored.
		If _isInitialized Then

			' The checked state, the DendroPicture control and the constant 0 are passed to
			' ApplyPictureDisplayMode.
			ChartHelpers.ApplyPictureDisplayMode(Me.tbLegend.Checked, Me.DendroPicture, 0)
		End If
	End Sub

#End Region
End Class
End Namespace
