' Appends a message to an output form's text box, then, when the parameters carry rows, records a
' new metafile path. It can let the user edit the plot in a modal dialog before handing clones of
' the data to a plot job. AppendOutputAndPlot calls QueuePlotJob last, so an accepted edit of the
' input string reaches the job.
Option Strict Off
Option Explicit On
Imports TXTextControl
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win
Imports System.Windows
Imports System
Imports System.ComponentModel

Namespace Reporting
Partial Module PlotFrameLayout
#Region "Plotting"
	Private FirstReading As Double
	Private SecondReading As Double
	Private ThirdReading As Double

	Public Sub AppendOutputAndPlot(ByRef xAxisType As Integer, ByRef spParms As LegendStructures.SpInParmsType, ByRef plotData As LegendStructures.PlotArrayType(), ByRef metaFileCount As Integer, ByRef metaFileNames As String(), ByRef inString As String, ByRef outputForm As Object)
		' The text box is fetched through a late-bound property, appended to, then assigned back
		' through that same property.
		Dim outputBox As RichTextBox = CType(CallByName(outputForm, StringTable.ReadString(44044), CallType.Get), RichTextBox)
		StyleMapper.AppendLine(outputBox, spParms.OutMsg)
		CallByName(outputForm, StringTable.ReadString(44044), CallType.Set, outputBox)

		Dim folderName As String
		Dim fileName As String
		Dim plotForm As ZENDEZO.GSPlotFrm

		If (spParms.NumRows > 0) Then
			' The count grows before ReDim Preserve, so the new path lands at the new top index;
			' from 0 the array becomes size 2 and the name goes in index 1.
			metaFileCount += 1
			ReDim Preserve metaFileNames(metaFileCount)
			folderName = StringTable.ReadString(1115410)
			fileName = StringTable.ReadString(565155)
			metaFileNames(metaFileCount) = PathHelper.CombinePath(folderName, fileName)
			spParms.MetaFileName = metaFileNames(metaFileCount)

			If (spParms.EditInteractive <> 0) And (GlobalSettings.IsSaved = False) Then
				plotForm = AppHost.Forms.GSPlotFrm
				' The dialog gets clones rather than the caller's parameter and data objects.
				plotForm.PlotIn.SPL = CType(spParms.Clone(), LegendStructures.SpInParmsType)
				plotForm.PlotIn.SPL.GraphicsInitType = 2
				plotForm.PlotIn.InString = inString
				plotForm.PlotIn.XYData = CType(plotData.Clone(), LegendStructures.PlotArrayType())
				plotForm.PlotIn.XaxisType = xAxisType

				Dim result As DialogResult = AppHost.Forms.GSPlotFrm.ShowDialog()
				' inString is ByRef, so only an accepted dialog's edit flows back to the caller
				' and into the job.
				If Not AppHost.Forms.GSPlotFrm.Cancelled Then
					inString = plotForm.PlotIn.InString
				End If

				AppHost.Forms.GSPlotFrm.Dispose()
			End If

			QueuePlotJob(spParms, plotData, inString)
		End If
	End Sub

	Public Sub QueuePlotJob(ByRef spParms As LegendStructures.SpInParmsType, ByRef plotData As LegendStructures.PlotArrayType(), ByRef inString As String)
		Dim Plot As GroupSequentialPlotSetup.GSPlotInType
		Dim plotWorker As BackgroundWorker
		Dim plotSettings As GroupSequentialPlotSetup.GSPlotType
		Plot.SPL = CType(spParms.Clone(), LegendStructures.SpInParmsType)
		Plot.XYData = CType(plotData.Clone(), LegendStructures.PlotArrayType())
		Plot.InString = inString
		plotSettings.PlotSubType = spParms.PlotSubType

		plotSettings.LoadFromString(inString, spParms.GSParms)

		' Each job gets its own new worker.
		plotWorker = New BackgroundWorker()

		RenderPlot(Plot, plotSettings, plotWorker)
	End Sub
#End Region
End Module
End Namespace
