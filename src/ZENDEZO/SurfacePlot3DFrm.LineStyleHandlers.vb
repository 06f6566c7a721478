' Routes click and layout events from the form's split buttons that edit line styles on a 3D
' surface plot. The click handler matches the sender's name against each known button and records
' a numeric code in _ghostAction. It then opens AxisHelper's line style dialog on the matching
' line data of SurfacePlot, writes the button back to its property and redraws the plot. Grid
' edits on one axis of a pair are copied onto the other so both stay alike. The layout handler
' picks a code from the sender and passes it to PlotRenderer3.ApplyStandardLayout.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class SurfacePlot3DFrm
	Inherits System.Windows.Forms.Form

#Region " Windows Control Code "

	''' <summary>
	''' Each branch runs the same steps in the same order: set _ghostAction, fetch the button, and
	''' show the dialog with a StringTable title and the target line data. It then assigns the local
	''' back to the button's property. Branches are tested top to bottom and only the first name
	''' match runs. If no name matches, no dialog opens, but the plot is still refreshed.
	''' </summary>
	Private Sub HandleLineStyleClick(ByVal sender As Object, ByVal e As System.EventArgs)
		' DirectCast throws InvalidCastException if this handler is wired to a control that is not
		' a SplitButton.
		Dim button = DirectCast(sender, SplitButton)
		Dim name = button.Name
		Dim styleButton As Button

		'Line settings
		If name = GetSplitButton().Name Then
			' _ghostAction is set before the dialog opens, so it already names the element being
			' edited while the dialog runs.
			_ghostAction = 50
			styleButton = GetSplitButton()
			' The surface line branch passes no add-ends value, unlike the axis branches, so it
			' calls a different overload of the dialog method.
			AxisHelper.ShowLineStyle3DDialog(0, StringTable.ReadString(495790), styleButton, SurfacePlot.SurfaceLine, FormType)
			SplitButton = DirectCast(styleButton, SplitButton)
		ElseIf name = GetSplitButton1().Name Then
			_ghostAction = 301
			styleButton = GetSplitButton1()
			' Axis branches pass both the axis line and its LineAddEnds value to the dialog.
			AxisHelper.ShowLineStyle3DDialog(0, StringTable.ReadString(348460), styleButton, SurfacePlot.Axis(0).Line, SurfacePlot.Axis(0).LineAddEnds, FormType)
			SplitButton1 = DirectCast(styleButton, SplitButton)
		ElseIf name = GetSplitButton7().Name Then
			_ghostAction = 302
			styleButton = GetSplitButton7()
			AxisHelper.ShowLineStyle3DDialog(0, StringTable.ReadString(348509), styleButton, SurfacePlot.Axis(1).Line, SurfacePlot.Axis(1).LineAddEnds, FormType)
			SplitButton7 = DirectCast(styleButton, SplitButton)
		ElseIf name = GetSplitButton8().Name Then
			_ghostAction = 303
			styleButton = GetSplitButton8()
			' Button numbering does not follow axis order: SplitButton8 edits Axis(3) while
			' SplitButton22 edits Axis(2). Check the index, not the button name, when changing an
			' axis branch.
			AxisHelper.ShowLineStyle3DDialog(0, StringTable.ReadString(348556), styleButton, SurfacePlot.Axis(3).Line, SurfacePlot.Axis(3).LineAddEnds, FormType)
			SplitButton8 = DirectCast(styleButton, SplitButton)
		ElseIf name = GetSplitButton22().Name Then
			_ghostAction = 304
			styleButton = GetSplitButton22()
			AxisHelper.ShowLineStyle3DDialog(0, StringTable.ReadString(348603), styleButton, SurfacePlot.Axis(2).Line, SurfacePlot.Axis(2).LineAddEnds, FormType)
			SplitButton22 = DirectCast(styleButton, SplitButton)
		ElseIf name = GetAxis5LineButton().Name Then
			_ghostAction = 309
			styleButton = GetAxis5LineButton()
			AxisHelper.ShowLineStyle3DDialog(0, StringTable.ReadString(348652), styleButton, SurfacePlot.Axis(4).Line, SurfacePlot.Axis(4).LineAddEnds, FormType)
			Axis5LineButton = DirectCast(styleButton, SplitButton)
		ElseIf name = GetSplitButton4().Name Then
			'Major
			_ghostAction = 305
			styleButton = GetSplitButton4()
			AxisHelper.ShowLineStyle3DDialog(0, StringTable.ReadString(348701), styleButton, SurfacePlot.Axis(0).GridMajor.Line, SurfacePlot.Axis(0).GridMajor.LineAddEnds, FormType)
			SplitButton4 = DirectCast(styleButton, SplitButton)
			' After the dialog edits the major grid of Axis(0), Axis(1) receives a clone of that
			' line. Both axes' major grids stay matching while edits go through Axis(0) alone.
			SurfacePlot.Axis(1).GridMajor.Line = CType(SurfacePlot.Axis(0).GridMajor.Line.Clone(), LegendStructures.LineGroupsStructure)
		ElseIf name = GetSplitButton3().Name Then
			'Minor
			_ghostAction = 306
			styleButton = GetSplitButton3()
			AxisHelper.ShowLineStyle3DDialog(0, StringTable.ReadString(348768), styleButton, SurfacePlot.Axis(0).GridMinor.Line, SurfacePlot.Axis(0).GridMinor.LineAddEnds, FormType)
			SplitButton3 = DirectCast(styleButton, SplitButton)
			SurfacePlot.Axis(1).GridMinor.Line = CType(SurfacePlot.Axis(0).GridMinor.Line.Clone(), LegendStructures.LineGroupsStructure)
		ElseIf name = GetSplitButton6().Name Then
			'Major
			_ghostAction = 307
			styleButton = GetSplitButton6()
			AxisHelper.ShowLineStyle3DDialog(0, StringTable.ReadString(348835), styleButton, SurfacePlot.Axis(2).GridMajor.Line, SurfacePlot.Axis(2).GridMajor.LineAddEnds, FormType)
			SplitButton6 = DirectCast(styleButton, SplitButton)
			' The same pairing holds for Axis(2) and Axis(3): the grid of the third axis is copied
			' onto the fourth. Axis(4)'s grids below are edited on their own, with nothing copied.
			SurfacePlot.Axis(3).GridMajor.Line = CType(SurfacePlot.Axis(2).GridMajor.Line.Clone(), LegendStructures.LineGroupsStructure)
		ElseIf name = GetSplitButton5().Name Then
			'Minor
			_ghostAction = 308
			styleButton = GetSplitButton5()
			AxisHelper.ShowLineStyle3DDialog(0, StringTable.ReadString(348902), styleButton, SurfacePlot.Axis(2).GridMinor.Line, SurfacePlot.Axis(2).GridMinor.LineAddEnds, FormType)
			SplitButton5 = DirectCast(styleButton, SplitButton)
			SurfacePlot.Axis(3).GridMinor.Line = CType(SurfacePlot.Axis(2).GridMinor.Line.Clone(), LegendStructures.LineGroupsStructure)
		ElseIf name = Axis5GridMajorButton.Name Then
			'Major
			_ghostAction = 310
			styleButton = Axis5GridMajorButton
			AxisHelper.ShowLineStyle3DDialog(0, StringTable.ReadString(348969), styleButton, SurfacePlot.Axis(4).GridMajor.Line, SurfacePlot.Axis(4).GridMajor.LineAddEnds, FormType)
			Axis5GridMajorButton = DirectCast(styleButton, SplitButton)
		ElseIf name = Axis5GridMinorButton.Name Then
			'Minor
			_ghostAction = 311
			styleButton = Axis5GridMinorButton
			AxisHelper.ShowLineStyle3DDialog(0, StringTable.ReadString(349036), styleButton, SurfacePlot.Axis(4).GridMinor.Line, SurfacePlot.Axis(4).GridMinor.LineAddEnds, FormType)
			Axis5GridMinorButton = DirectCast(styleButton, SplitButton)
		ElseIf name = GetSplit02().Name Then
			'Background frame
			_ghostAction = 329
			styleButton = GetSplit02()
			' This is the only branch that passes 1 as the first dialog argument; the other
			' branches pass 0.
			AxisHelper.ShowLineStyle3DDialog(1, StringTable.ReadString(55907), styleButton, SurfacePlot.PlotData.BackgroundFrame, SurfacePlot.PlotData.BackgroundFrameAddEnds, FormType)
			Split02 = DirectCast(styleButton, SplitButton)
		ElseIf name = GetSplitButton13().Name Then
			'Legends
			_ghostAction = 319
			styleButton = GetSplitButton13()
			AxisHelper.ShowLineStyle3DDialog(0, StringTable.ReadString(55964), styleButton, SurfacePlot.Legend.Frame, SurfacePlot.Legend.FrameAddEnds, FormType)
			SplitButton13 = DirectCast(styleButton, SplitButton)
		ElseIf name = GetSplitButton08().Name Then
			'Walls
			_ghostAction = 350
			styleButton = GetSplitButton08()
			' Wall branches pass only Wall(i).LineGroups with no add-ends value. The six wall
			' buttons map to Wall(0) through Wall(5) in the order listed.
			AxisHelper.ShowLineStyle3DDialog(0, StringTable.ReadString(79018), styleButton, SurfacePlot.Wall(0).LineGroups, FormType)
			SplitButton08 = DirectCast(styleButton, SplitButton)
		ElseIf name = GetSplitButton06().Name Then
			_ghostAction = 351
			styleButton = GetSplitButton06()
			AxisHelper.ShowLineStyle3DDialog(0, StringTable.ReadString(79075), styleButton, SurfacePlot.Wall(1).LineGroups, FormType)
			SplitButton06 = DirectCast(styleButton, SplitButton)
		ElseIf name = GetSplitButton04().Name Then
			_ghostAction = 352
			styleButton = GetSplitButton04()
			AxisHelper.ShowLineStyle3DDialog(0, StringTable.ReadString(79134), styleButton, SurfacePlot.Wall(2).LineGroups, FormType)
			SplitButton04 = DirectCast(styleButton, SplitButton)
		ElseIf name = GetSplitButton02().Name Then
			_ghostAction = 353
			styleButton = GetSplitButton02()
			AxisHelper.ShowLineStyle3DDialog(0, StringTable.ReadString(79183), styleButton, SurfacePlot.Wall(3).LineGroups, FormType)
			SplitButton02 = DirectCast(styleButton, SplitButton)
		ElseIf name = GetSplitButton10().Name Then
			_ghostAction = 354
			styleButton = GetSplitButton10()
			AxisHelper.ShowLineStyle3DDialog(0, StringTable.ReadString(79236), styleButton, SurfacePlot.Wall(4).LineGroups, FormType)
			SplitButton10 = DirectCast(styleButton, SplitButton)
		ElseIf name = GetSplitButton12().Name Then
			_ghostAction = 355
			styleButton = GetSplitButton12()
			AxisHelper.ShowLineStyle3DDialog(0, StringTable.ReadString(79295), styleButton, SurfacePlot.Wall(5).LineGroups, FormType)
			SplitButton12 = DirectCast(styleButton, SplitButton)
		End If

		' Runs after whichever branch matched, so the dialog's result is drawn without any further
		' call from the caller.
		RefreshPlot(False)
	End Sub

	''' <summary>
	''' Gives Split02, the background frame button, layout code 4 and any other sender code 0, then
	''' applies the standard layout to the sender.
	''' </summary>
	Private Sub HandleSplitButtonLayout(ByVal sender As Object, ByVal e As System.EventArgs)
		Dim button = DirectCast(sender, SplitButton)
		Dim name = button.Name

		Dim which As Integer = 0

		If name = GetSplit02().Name Then
			which = 4
		Else
			which = 0
		End If

		' The sender is cast again here rather than reusing button; both refer to the same
		' SplitButton.
		PlotRenderer3.ApplyStandardLayout(which, DirectCast(sender, SplitButton))

	End Sub


#End Region

End Class
End Namespace
