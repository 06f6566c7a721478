' Writes a plot's output message into a notes box on a late-bound form, registers a file name for
' the plot, and, when requested, shows a modal dialog where the settings string can be edited.
' ShowPlotDialog then passes that string, edited or not, to StartPlotWorker, which assembles
' DrawPlot's inputs from Clone results of the parameters and data.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Namespace Reporting
Partial Module PlotTypes


	Public Sub ShowPlotDialog(ByRef d As LegendStructures.SpInParmsType, ByRef e() As LegendStructures.PlotArrayType,  ByRef g As Integer, ByRef i() As String,  ByRef j As String,  ByRef m As Object)

		' Late binding through Object relies on Option Strict Off; the notes box is read, appended
		' to, and assigned back.
		Dim n As Object = m
		Dim o As System.Windows.Forms.RichTextBox = n.RichTextBox_Notes
		StyleMapper.AppendLine(o, d.OutMsg)
		n.RichTextBox_Notes = o

		'"'Add name of plot to plot list
		If d.NumRows > 0 Then
			'"'Create a unique name for the plot
			g = g + 1
			' The counter grows first, so g 0 becomes 1 and the new name lands at index 1.
			ReDim Preserve i(g)
			' Subtypes 32 and 33 get single-file names; every other subtype gets the comparison
			' name.
			If d.PlotSubType = 32 Then
				i(g) = PathHelper.CombinePath("p1-Deming-File1",  "File1")
			ElseIf d.PlotSubType = 33 Then
				i(g) = PathHelper.CombinePath("p2-Deming-File2",  "File1")
			Else
				i(g) = PathHelper.CombinePath("p0-Deming-File1vsFile2",  "File1")
			End If

			d.MetaFileName = i(g)

			' Both conditions are evaluated; the dialog appears only for interactive edits while
			' GlobalSettings.IsSaved is false.
			If d.EditInteractive <> 0 And Not GlobalSettings.IsSaved Then
				Dim DialogForm As ZENDEZO.DemingRegPlotFrm = AppHost.Forms.GetDemingRegPlotFrm()
				DialogForm._plotInput.SPL = d.Clone()
				DialogForm._plotInput.SPL.GraphicsInitType = 2
				DialogForm._plotInput.InString = j
				DialogForm._plotInput.XYData = e.Clone()
				Dim result As DialogResult = AppHost.Forms.GetDemingRegPlotFrm().ShowDialog
				' The edited string reaches the caller through ByRef j only when _flagA is false.
				If Not AppHost.Forms.GetDemingRegPlotFrm()._flagA Then j = DialogForm._plotInput.InString
				AppHost.Forms.GetDemingRegPlotFrm().Dispose()
			End If

			' Runs whether or not the dialog was shown.
			StartPlotWorker(d, e, j)
		End If
	End Sub

	Public Sub StartPlotWorker(ByRef d As LegendStructures.SpInParmsType, ByRef e() As LegendStructures.PlotArrayType, ByRef g As String)


		Dim inputData As New _
				DRPlotInType With {.SPL = d.Clone, _
				.XYData = e.Clone, _
				.InString = g}
		Dim dataInitData As New DRPlotType
		' PlotSubType is set before the settings string is parsed.
		dataInitData.PlotSubType = d.PlotSubType
		dataInitData.ParseSettings(g)
		Dim bw As New BackgroundWorker()
		DrawPlot(inputData, dataInitData, bw)

	End Sub

End Module
End Namespace
