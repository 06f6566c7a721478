' Handles the file, help and styling events of a 3D scatter-plot settings dialog. Saving writes
' the text form of the current plot settings to a file the user picks. OK copies those settings
' into _plotSettings.InString and closes; Cancel closes without copying. _flag1 ends False after
' OK and True after Cancel. Choosing an entry in one of the split buttons restyles the matching
' line of Plot, then redraws the chart.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlot3DFrm
	Inherits Form

#Region " Write to Output File "

	Private Sub ExportDataClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_File_Save.Click
		Dim oSave As SaveFileDialog = New SaveFileDialog
		With oSave
			.Filter = StringTable.ReadString(348184)
			.Title = StringTable.ReadString(348354)
			' The suggested name is a fixed prefix followed by GlobalSettings.MinimumTrialCount,
			' which goes up by one after each confirmed save, so a count of 3 suggests prefix3 and
			' the next save suggests prefix4.
			.FileName = StringTable.ReadString(348423) & CStr(GlobalSettings.MinimumTrialCount)
			.InitialDirectory = GlobalSettings.CategoryNameFormat
			If .ShowDialog() = DialogResult.OK Then
				' The chosen folder is stored back into GlobalSettings.CategoryNameFormat and
				' becomes the starting folder next time; cancelling the dialog writes nothing and
				' leaves both settings unchanged.
				GlobalSettings.CategoryNameFormat = PathHelper.GetDirectoryPath(.FileName)
				GlobalSettings.MinimumTrialCount = GlobalSettings.MinimumTrialCount + 1
				' False overwrites an existing file instead of appending to it.
				Dim fileWriter As System.IO.StreamWriter = New System.IO.StreamWriter(oSave.FileName, False)
				fileWriter.Write(FormatTextConverter.FormatText(Plot.SaveSettings()))
				fileWriter.Close()
			End If
		End With
	End Sub


	Private Sub OkClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Btn_OK.Click, Menu_File_OK.Click
		_flag1 = False
		' The settings are captured before Close, while Plot still holds the user's edits.
		_plotSettings.InString = Plot.SaveSettings()
		Me.Close()
	End Sub


	Private Sub CancelClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click, Menu_File_Cancel.Click
		_flag1 = True
		Me.Close()
	End Sub


	Private Sub OpenHelpClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_Help_Plot.Click
		' The two help handlers differ only in the topic string read from the string table.
		Dim helpString As String = StringTable.ReadString(158889)
		Dim rootDir As Integer = 0
		HelpLauncher.OpenHelpTopic(helpString, rootDir)
	End Sub


	Private Sub OpenGuideClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_Help_CommonComponents.Click
		Dim helpString As String = StringTable.ReadString(55222)
		Dim rootDir As Integer = 0
		HelpLauncher.OpenHelpTopic(helpString, rootDir)
	End Sub


	''' <summary>
	''' Shared selection handler for the style split buttons. The sender is matched by Name against
	''' each getter; the chosen style is passed to DrawStyledLinePreview together with the line it
	''' controls, and the button is stored back in its field. If no name matches, no line is
	''' restyled, but the chart is still redrawn.
	''' </summary>
	Private Sub OnSplitButtonSelected(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Dim SenderInt As SplitButton = eventSender
		' Styles are one-based, so the first entry (SelectedIndex 0) gives style 1.
		Dim Index As Integer = SenderInt.SelectedIndex + 1
		Dim sName As String = SenderInt.Name
		Dim button As SplitButton
		Select Case sName
			Case GetSplitButton022().Name
				button = GetSplitButton022()
				PlotRenderer3.DrawStyledLinePreview(Index, button, Plot.PlotData.BackgroundFrame)
				SplitButton022 = button
			Case GetSplitButton1().Name
				button = GetSplitButton1()
				PlotRenderer3.DrawStyledLinePreview(Index, button, Plot.Line45.Line)
				SplitButton1 = button
			Case GetSplitButton01().Name
				button = GetSplitButton01()
				PlotRenderer3.DrawStyledLinePreview(Index, button, Plot.Axis(0).Line)
				SplitButton01 = button
			Case GetSplitButton12().Name
				button = GetSplitButton12()
				PlotRenderer3.DrawStyledLinePreview(Index, button, Plot.Axis(1).Line)
				SplitButton12 = button
			Case GetSplitButton23().Name
				button = GetSplitButton23()
				PlotRenderer3.DrawStyledLinePreview(Index, button, Plot.Axis(3).Line)
				SplitButton23 = button
			Case GetSplitButton023().Name
				button = GetSplitButton023()
				PlotRenderer3.DrawStyledLinePreview(Index, button, Plot.Axis(2).Line)
				SplitButton023 = button
			Case GetSplitButtonSlot39().Name
				button = GetSplitButtonSlot39()
				PlotRenderer3.DrawStyledLinePreview(Index, button, Plot.Axis(4).Line)
				SplitButtonSlot39 = button
			Case GetSplitButton().Name
				button = GetSplitButton()
				PlotRenderer3.DrawStyledLinePreview(Index, button, Plot.Legend.Frame)
				SplitButton = button
			Case GetSplitButton04().Name
				button = GetSplitButton04()
				PlotRenderer3.DrawStyledLinePreview(Index, button, Plot.Axis(0).GridMajor.Line)
				SplitButton04 = button
				' A clone is assigned, so Axis(1) takes the same grid style as Axis(0) without
				' sharing the same line object; later edits to one do not change the other.
				' Axis(2) and Axis(3) are paired the same way below.
				Plot.Axis(1).GridMajor.Line = Plot.Axis(0).GridMajor.Line.Clone
			Case GetSplitButton03().Name
				button = GetSplitButton03()
				PlotRenderer3.DrawStyledLinePreview(Index, button, Plot.Axis(0).GridMinor.Line)
				SplitButton03 = button
				Plot.Axis(1).GridMinor.Line = Plot.Axis(0).GridMinor.Line.Clone
			Case GetSplitButton06().Name
				button = GetSplitButton06()
				PlotRenderer3.DrawStyledLinePreview(Index, button, Plot.Axis(2).GridMajor.Line)
				SplitButton06 = button
				Plot.Axis(3).GridMajor.Line = Plot.Axis(2).GridMajor.Line.Clone
			Case GetSplitButton05().Name
				button = GetSplitButton05()
				PlotRenderer3.DrawStyledLinePreview(Index, button, Plot.Axis(2).GridMinor.Line)
				SplitButton05 = button
				Plot.Axis(3).GridMinor.Line = Plot.Axis(2).GridMinor.Line.Clone
			' Axis(4) grid lines are styled on their own and copied to no other axis.
			Case GetSplitButton24().Name
				button = GetSplitButton24()
				PlotRenderer3.DrawStyledLinePreview(Index, button, Plot.Axis(4).GridMajor.Line)
				SplitButton24 = button
			Case GetSplitButton22().Name
				button = GetSplitButton22()
				PlotRenderer3.DrawStyledLinePreview(Index, button, Plot.Axis(4).GridMinor.Line)
				SplitButton22 = button
			Case GetSplitButton02().Name
				button = GetSplitButton02()
				' Each of the six walls, indexes 0 to 5, has its own button.
				PlotRenderer3.DrawStyledLinePreview(Index, button, Plot.Wall(0).LineGroups)
				SplitButton02 = button
			Case GetSplitButton94().Name
				button = GetSplitButton94()
				PlotRenderer3.DrawStyledLinePreview(Index, button, Plot.Wall(1).LineGroups)
				SplitButton94 = button
			Case GetSplitButton70().Name
				button = GetSplitButton70()
				PlotRenderer3.DrawStyledLinePreview(Index, button, Plot.Wall(2).LineGroups)
				SplitButton70 = button
			Case GetSplitButton54().Name
				button = GetSplitButton54()
				PlotRenderer3.DrawStyledLinePreview(Index, button, Plot.Wall(3).LineGroups)
				SplitButton54 = button
			Case GetSplitButton26().Name
				button = GetSplitButton26()
				PlotRenderer3.DrawStyledLinePreview(Index, button, Plot.Wall(4).LineGroups)
				SplitButton26 = button
			Case GetSplitButton42().Name
				button = GetSplitButton42()
				PlotRenderer3.DrawStyledLinePreview(Index, button, Plot.Wall(5).LineGroups)
				SplitButton42 = button
		End Select
		' Runs after every selection, so the chart always reflects the newly chosen style.
		RedrawChart(False)
	End Sub

#End Region

End Class
End Namespace
