' Computes agreement statistics for a set of differences and drives the agreement plot.
' ComputeAgreementLimits fills an AgreementType from a group's N, mean and SD: limits at mean ±
' LmtMultiplier·SD, plus confidence bounds on each limit and on the mean. ShowAgreementPlot
' appends the output message to the caller's notes box, registers a new metafile name and may let
' the user edit settings in a modal form. It then calls BuildAndRunPlot, which packs the inputs
' into plot structures for Render; InString carries the plot settings through each step.
Option Strict Off
Option Explicit On

Imports System.ComponentModel

Namespace Reporting
Partial Module PlotLayout

    Public Sub ComputeAgreementLimits(ByVal Means1 As MeanType, ByVal Means2 As MeanType, ByRef GrpMeanType As MeanType, ByRef EquivalenceType As EquivalenceType, ByRef Agree As AgreementType)

		Dim SEMean As Double

		'Begin;
		If GrpMeanType.N < 1 Then Return
		' With N below 1 the method returns before this, so Agree, including DataFlag, is left as
		' it was.
		Agree.SampleSize = GrpMeanType.N
		Agree.DiffMean = GrpMeanType.Mean
		Agree.DiffSD = GrpMeanType.StdDev

		'Line Limits-Absolute("Diff") or Relative;
		Agree.LowLimit = -1.7E+308
		' -1.7E+308 marks a value as not computed, and with N of 1 these markers are what the
		' caller gets.
		Agree.LowLimitLCL = -1.7E+308
		Agree.LowLimitUCL = -1.7E+308
		Agree.UpLimitLCL = -1.7E+308
		Agree.UpLimitUCL = -1.7E+308
		Agree.DiffMeanLCL = -1.7E+308
		Agree.DiffMeanUCL = -1.7E+308
		Agree.TMult = 0
		Agree.SDLimit = -1.7E+308

		'Exit If N <2;
		If Agree.SampleSize <= 1 Then Return

		'Average line ("Diff") limits first;
		Agree.LowLimit = Agree.DiffMean - Math.Abs(Agree.DiffSD * Agree.LmtMultiplier)
		Agree.UpLimit = Agree.DiffMean + Math.Abs(Agree.DiffSD * Agree.LmtMultiplier)
		Agree.TMult = Math.Abs(DistributionFunctions.ComputeQuantile(Agree.CIAlpha / 2, Agree.SampleSize - 1))
		' The factor is 1/N + k²/(2N−2); with N=10 and k=1.96 it is 0.1 + 0.2134 = 0.3134, and its
		' square root, about 0.56, is then scaled by DiffSD.
		Agree.SDLimit = (1 / Agree.SampleSize) + ((Agree.LmtMultiplier * Agree.LmtMultiplier) / (Agree.SampleSize + Agree.SampleSize - 2))
		Agree.SDLimit = Math.Sqrt(Math.Abs(Agree.SDLimit)) * Agree.DiffSD
		SEMean = Agree.DiffSD / Math.Sqrt(Agree.SampleSize)
		' Each limit gets a band of ±TMult·SDLimit, while the mean's band uses the smaller SEMean.
		Agree.LowLimitLCL = Agree.LowLimit - (Agree.SDLimit * Agree.TMult)
		Agree.LowLimitUCL = Agree.LowLimit + (Agree.SDLimit * Agree.TMult)
		Agree.UpLimitLCL = Agree.UpLimit - (Agree.SDLimit * Agree.TMult)
		Agree.UpLimitUCL = Agree.UpLimit + (Agree.SDLimit * Agree.TMult)
		Agree.DiffMeanLCL = Agree.DiffMean - (SEMean * Agree.TMult)
		Agree.DiffMeanUCL = Agree.DiffMean + (SEMean * Agree.TMult)
		' DataFlag is set only here, after a full computation.
		Agree.DataFlag = 1

	End Sub

    Public Sub ShowAgreementPlot(ByRef SPL As SpInParmsType, ByRef XYData() As PlotArrayType, ByRef NumMetaFiles As Integer, ByRef Metafn() As String, ByRef InString As String, ByRef Outbox As Object)

		Dim OutMsg As RichTextBox
		Dim ThisForm As Object

		'Add Output;
		ThisForm = Outbox
		OutMsg = ThisForm.RichTextBox_Notes
		StyleMapper.AppendLine(OutMsg, SPL.OutMsg)
		ThisForm.RichTextBox_Notes = OutMsg

		Dim FnPart1, FnPart2 As String
		Dim PlotForm As ZENDEZO.BAPlotFrm

		'Plot;
		If SPL.NumRows <= 0 Then Return
		' Metafn is used from index 1 upward, so each call grows the array by one slot.
		NumMetaFiles = NumMetaFiles + 1
		ReDim Preserve Metafn(NumMetaFiles)
		FnPart1 = "SCT"
		FnPart2 = ".wmf"
		Metafn(NumMetaFiles) = PathHelper.CombinePath(FnPart1, FnPart2)
		SPL.MetaFileName = Metafn(NumMetaFiles)
		If SPL.EditInteractive <> 0 And Not GlobalSettings.IsSaved Then
			PlotForm = My.Forms.BAPlotFrm
			PlotForm._plotInType.SpInParms = SPL.Clone()
			PlotForm._plotInType.SpInParms.GraphicsInitType = 2
			PlotForm._plotInType.InString = InString
			PlotForm._plotInType.XYData = XYData.Clone()
			My.Forms.BAPlotFrm.ShowDialog()
			' The edited settings are copied back only when the form leaves _plotFlag false.
			If Not My.Forms.BAPlotFrm._plotFlag Then InString = PlotForm._plotInType.InString
			My.Forms.BAPlotFrm.Dispose()
		End If

		'Plot or edit;
		BuildAndRunPlot(SPL, XYData, InString)

	End Sub

    Public Sub BuildAndRunPlot(ByRef SPL As SpInParmsType, ByRef XYData() As PlotArrayType, ByRef InString As String)

		Dim BAPlotI As BAPlotInType
		Dim BAPlotR As BAPlotType
		Dim bw As BackgroundWorker

		'Initialize;
		BAPlotI = New BAPlotInType()
		BAPlotI.SpInParms = SPL.Clone()
		BAPlotI.XYData = XYData.Clone()
		BAPlotI.InString = InString
		' PlotSubType is set before LoadFromString reads the settings from InString.
		BAPlotR = New BAPlotType With {.PlotSubType = SPL.PlotSubType}
		BAPlotR.LoadFromString(InString)
		bw = New BackgroundWorker()

		'Plot;
		Render(BAPlotI, BAPlotR, bw)

	End Sub

End Module
End Namespace
