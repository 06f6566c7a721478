' Handles the pie chart dialog's save, OK, Cancel, help and line-format events, all working on the
' shared _pieChart object. Save writes the serialized chart as text to a file the user picks. OK
' copies the serialized chart into ChartInput.InString before closing, while Cancel closes without
' doing so. Each line-format split button sends its chosen style to one part of _pieChart through
' PlotRenderer3.DrawLinePreview, and every selection then starts a background render.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class PieChartFrm
	Inherits System.Windows.Forms.Form

#Region "FROM AND TO STRING"
	Private Sub SaveChartToFile(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_File_Save.Click
		Dim PieStream As IO.StreamWriter
		' The suggested name is "ncsspie" plus the counter, so with MinimumTrialCount at 3 it
		' offers ncsspie3.
		Dim PieDlg As New SaveFileDialog
		With PieDlg
			.Filter = "*.pcx  (*.pcx)  |*.pcx"
			.Title = "Save RENLEVO Pie Chart File"
			.FileName = "ncsspie" + CStr(GlobalSettings.MinimumTrialCount)
			.InitialDirectory = GlobalSettings.CategoryNameFormat
			' The folder and counter change only on OK, so cancelling offers the same name next
			' time.
			If .ShowDialog() = Windows.Forms.DialogResult.OK Then
				GlobalSettings.CategoryNameFormat = PathHelper.GetPath(.FileName)
				GlobalSettings.MinimumTrialCount = GlobalSettings.MinimumTrialCount + 1
				' False means an existing file is overwritten, not appended to.
				PieStream = New IO.StreamWriter(PieDlg.FileName, False)
				PieStream.Write(FormatTextConverter.ConvertToText(_pieChart.Serialize()))
				PieStream.Close()
			End If
		End With
	End Sub

	Private Sub ApplyClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click, Menu_File_OK.Click
		' OK clears _isDirty and Cancel sets it, so the two ways of closing leave opposite values.
		_isDirty = False
		' The chart is serialized before Close, so the stored string matches the last edits.
		ChartInput.InString = _pieChart.Serialize()
		Me.Close()
	End Sub
	Private Sub CancelClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click, Menu_File_Cancel.Click
		_isDirty = True
		Me.Close()
	End Sub

	Private Sub OpenHelpClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_Help_Plot.Click
		' The help topic is read from the string table by its id, not hard-coded.
		Dim Topic As String = StringTable.ReadString(314538)
		Call HelpLauncher.OpenHelpTopic(Topic, 0)
	End Sub
	Private Sub OpenTutorialClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_Help_CommonComponents.Click
		Dim Topic As String = StringTable.ReadString(55222)
		Call HelpLauncher.OpenHelpTopic(Topic, 0)
	End Sub

	Private Sub SplitButtonClick(ByVal sender As Object, ByVal e As System.EventArgs)
		Dim MyButton As SplitButton
		' The sender must be a SplitButton, or CType throws InvalidCastException.
		MyButton = CType(sender, SplitButton)
		Call PlotRenderer3.ConfigureSplitButton(MyButton)
	End Sub

	Private Sub ApplyLineFormatSelection(ByVal sender As Object, ByVal e As System.EventArgs)
		Dim MyButton As SplitButton
		MyButton = CType(sender, SplitButton)
		' SelectedIndex is zero-based and is shifted up by one, so the first item gives 1 and no
		' selection (-1) gives 0.
		Dim Index As Integer = MyButton.SelectedIndex + 1
		Dim ButtonName As String = MyButton.Name
		' Buttons are matched by Name, and only the first matching branch runs.
		If ButtonName = SplitButtonFirst.Name Then
			Call PlotRenderer3.DrawLinePreview(Index, SplitButtonFirst, _pieChart.PlotData.BackgroundFrame)
		ElseIf ButtonName = SplitButton01.Name Then
			Call PlotRenderer3.DrawLinePreview(Index, SplitButton01, _pieChart.Axis(0).Line)
		ElseIf ButtonName = SplitButton11.Name Then
			Call PlotRenderer3.DrawLinePreview(Index, SplitButton11, _pieChart.Axis(1).Line)
		ElseIf ButtonName = SplitButton12.Name Then
			Call PlotRenderer3.DrawLinePreview(Index, SplitButton12, _pieChart.Axis(2).Line)
		ElseIf ButtonName = SplitButton02.Name Then
			Call PlotRenderer3.DrawLinePreview(Index, SplitButton02, _pieChart.Axis(3).Line)
		ElseIf ButtonName = ExportSplitButton.Name Then
			Call PlotRenderer3.DrawLinePreview(Index, ExportSplitButton, _pieChart.Legend.Frame)
		ElseIf ButtonName = SplitButton06.Name Then
			Call PlotRenderer3.DrawLinePreview(Index, SplitButton06, _pieChart.Axis(0).GridMajor.Line)
			' Axis 1 gets a clone of axis 0's major grid line, so both axes show the same format.
			' The minor grid and the axis 3 to axis 2 branches below work the same way.
			_pieChart.Axis(1).GridMajor.Line = CType(_pieChart.Axis(0).GridMajor.Line.Clone(), LegendStructures.LineGroupsStructure)
		ElseIf ButtonName = SplitButton05.Name Then
			Call PlotRenderer3.DrawLinePreview(Index, SplitButton05, _pieChart.Axis(0).GridMinor.Line)
			_pieChart.Axis(1).GridMinor.Line = CType(_pieChart.Axis(0).GridMinor.Line.Clone(), LegendStructures.LineGroupsStructure)
		ElseIf ButtonName = SplitButton10.Name Then
			Call PlotRenderer3.DrawLinePreview(Index, SplitButton10, _pieChart.Axis(3).GridMajor.Line)
			_pieChart.Axis(2).GridMajor.Line = CType(_pieChart.Axis(3).GridMajor.Line.Clone(), LegendStructures.LineGroupsStructure)
		ElseIf ButtonName = SplitButton09.Name Then
			Call PlotRenderer3.DrawLinePreview(Index, SplitButton09, _pieChart.Axis(3).GridMinor.Line)
			_pieChart.Axis(2).GridMinor.Line = CType(_pieChart.Axis(3).GridMinor.Line.Clone(), LegendStructures.LineGroupsStructure)
		ElseIf ButtonName = SplitButton04.Name Then
			Call PlotRenderer3.DrawLinePreview(Index, SplitButton04, _pieChart.GridLine1(1).Line)
		ElseIf ButtonName = SplitButton03.Name Then
			Call PlotRenderer3.DrawLinePreview(Index, SplitButton03, _pieChart.GridLine2(1).Line)
		ElseIf ButtonName = SplitButton08.Name Then
			Call PlotRenderer3.DrawLinePreview(Index, SplitButton08, _pieChart.GridLine1(0).Line)
		ElseIf ButtonName = SplitButton07.Name Then
			Call PlotRenderer3.DrawLinePreview(Index, SplitButton07, _pieChart.GridLine2(0).Line)
		ElseIf ButtonName = SplitButtonMain.Name Then
			' The series index is shifted up by one, so list item 0 edits Line(1).
			Call PlotRenderer3.DrawLinePreview(Index, SplitButtonMain, _pieChart.Line(CheckedListBox16.SelectedIndex + 1).Line)
		ElseIf ButtonName = BtnConnectingLineFormat.Name Then
			Call PlotRenderer3.DrawLinePreview(Index, BtnConnectingLineFormat, _pieChart.ConnectingLines.GLine(0).LineFormat)
		ElseIf ButtonName = BtnGLineCustomConnectingLineFormat.Name Then
			' GLine(0) is the shared connecting-line format used above, so custom entries start at
			' GLine(1).
			Call PlotRenderer3.DrawLinePreview(Index, BtnGLineCustomConnectingLineFormat, _pieChart.ConnectingLines.GLine(CheckedList96.SelectedIndex + 1).LineFormat)
		End If
		' The render starts even when no button name matched.
		Call StartBackgroundRender()
	End Sub

#End Region

End Class
End Namespace
