' Builds a two-way dendrogram report that clusters along two axes, with an optional heatmap
' drawing and text tables. DblDendro(0) is loaded from the panel settings and standardized, then
' cloned into DblDendro(1) and DblDendro(2). DblDendro(2) is then reconfigured from further panel
' entries. Both clones pass through the same sequence: table load, distances, links, cluster
' assignment. Cancellation is polled between stages. Output is then written as a heatmap metafile,
' cluster, linkage and distance tables, and a settings report. Runtime errors jump to DblEnd and
' then resume at Finish, while a FormError raised during cluster reporting exits through Dun.
Imports System.ComponentModel
Imports Microsoft.VisualBasic.CompilerServices
Namespace Reporting
	Friend NotInheritable Class DendrogramReportBuilder
		Private SectionIndex As Integer
		Private StatusText As String
		Private DblDendro() As AnalysisModels.DblDendro1Type
		Private He As Reporting2.HeType
		Private ScatPlotIn As Reporting2.ScatPlotInType
		Private PanelStatus() As String
		Private Parms() As AnalysisModels.ClusterData
		''' <summary>
		''' Counts metafile names added to WmfName; BuildDendrogram never resets it, so it keeps
		''' growing across calls on the same instance.
		''' </summary>
		Private DendroWmfCnt As Integer
		Private SelectItems() As GroupSequentialModule.PanelItem
		''' <summary>
		''' Holds the panel array passed to BuildDendrogram, whose entries are read by fixed index
		''' for each setting below.
		''' </summary>
		Private PanelObjPtr() As Reporting2.PanelObjType
		Private PanelFrmPtr As ZENDEZO.PanelFrm
		Private NLinkages As Integer
		Private Sz As Integer

		''' <summary>
		''' NPanel selects the status strings loaded into PanelStatus. PanelObj and F are kept in
		''' fields so the AxisScaling2 helpers and the settings report can reach them.
		''' </summary>
		Friend Sub BuildDendrogram(ByRef NPanel As Integer, ByRef PanelObj() As Reporting2.PanelObjType, ByRef F As ZENDEZO.PanelFrm)
			Dim DblDendroData As PlotStructures.DblDendroStructure
			Dim DblDendroIn As PlotStructures.DendroInStructure
			Dim Action As String
			Dim HdLin As Integer = 282
			PanelObjPtr = PanelObj
			PanelFrmPtr = F

			AutoReportModule.InitRuler(He.TitleRuler)

			' SelectItems gets one item with fixed-size arrays before LoadSettings receives it
			' below.
			ReDim SelectItems(0)
			With SelectItems(0)
				ReDim .PageIndexes(9)
				ReDim .Ranks(9)
				ReDim .Weights2(9)
				ReDim .Pairs(10)
				ReDim .Buckets(9)
				ReDim .Masks(9)
				ReDim .Slots(9)
				ReDim .Shifts(1)
			End With

			' DblDendro is indexed 0 through 2 below, so this call must leave it with at least
			' three entries.
			AxisScaling2.InitPercentileArrays(2, DblDendro)
			ReDim Parms(0)

			' Ruler is sized to 10 so that Ruler(1), used for the title ruler, exists.
			ReDim DblDendro(0).WmfName(1)
			ReDim DblDendro(0).SectionList(1)
			ReDim DblDendro(0).Ruler(10)
			DblDendro(0).Proc = 1

			GlobalSettings.CurrentSheetFormat.Anchored = 0
			' The wait cursor is reset to Default on every exit path: Finish, DblEnd and Dun.
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
			GlobalSettings.UpdateErrorCode = 0

			StringTables2.LoadStringTable(NPanel, PanelStatus) 'Get the status of this graph so we can fill the form

			' Only errors from here on are routed to DblEnd; failures in the setup above are not
			' caught by this handler.
			On Error GoTo DblEnd
			DblDendro(0).OhmMode = 60

			AxisScaling2.LoadSettings(DblDendro(0), PanelObjPtr, SelectItems)
			' These two panel values later become the variable and row scale types, and together
			' they also select the heatmap label.
			Parms(0).LastIndex = CInt(PanelObjPtr(25).V(0))
			Parms(0).FirstIndex = CInt(PanelObjPtr(15).V(0))
			AxisScaling2.PrepareStandardizedMatrix(DblDendro(0), Parms(0))
			AutoReportModule.ResetDocumentState(He)

			' Record 0 is written before cloning, so both clones start from the standardized and
			' written state.
			CorrelationAnalysis.WriteDendrogram(0, 0, New String(43) {}, DblDendro(0), He)
			DblDendro(1) = DblDendro(0).Clone
			DblDendro(1).Index = 1
			DblDendro(2) = DblDendro(0).Clone
			DblDendro(2).Index = 2

			' Only record 2 is overridden from the panel. Record 1 keeps the settings that
			' LoadSettings gave record 0.
			DblDendro(2).MaxClusters = SpecialFunctions.ToDouble2(PanelObjPtr(16).V(0))
			DblDendro(2).ReportClusters = CInt(SpecialFunctions.ToDouble2(PanelObjPtr(16).V(0)))
			DblDendro(2).DistanceType = CInt(PanelObjPtr(24).V(0))
			DblDendro(2).ScaleType = 3
			' The panel value is zero-based and LinkType is one-based, so a panel value of 0 gives
			' LinkType 1 and selects Form(1) below.
			DblDendro(2).LinkType = CInt(PanelObjPtr(30).V(0) + 1)

			Dim LateArgs() As Object = {PanelObjPtr(21).V(0)}
			Dim LateCopyBack() As Boolean = {True}
			' The function name comes from the string table. With copy-back, any change the callee
			' makes to its argument is written back to panel entry 21.
			Dim LateResult As Object = NewLateBinding.LateGet(Nothing, GetType(Strings), StringTable.ReadString(456682), LateArgs, Nothing, Nothing, LateCopyBack)
			If LateCopyBack(0) Then PanelObjPtr(21).V(0) = LateArgs(0)
			Action = CStr(LateResult)
			' A match with the stored keyword sets AlphaType 1 with Alpha 0; any other text is
			' parsed as a number.
			If Action = StringTable.ReadString(971250) Then
				DblDendro(2).AlphaType = 1
				DblDendro(2).Alpha = 0.0#
			Else
				DblDendro(2).AlphaType = 0
				DblDendro(2).Alpha = SpecialFunctions.ToDouble2(Action)
			End If

			LateArgs = New Object() {PanelObjPtr(22).V(0)}
			LateCopyBack = New Boolean() {True}
			LateResult = NewLateBinding.LateGet(Nothing, GetType(Strings), StringTable.ReadString(456682), LateArgs, Nothing, Nothing, LateCopyBack)
			If LateCopyBack(0) Then PanelObjPtr(22).V(0) = LateArgs(0)
			Action = CStr(LateResult)
			If Action = StringTable.ReadString(971261) Then
				DblDendro(2).BetaType = 1
				DblDendro(2).Beta = 0.0#
			Else
				DblDendro(2).BetaType = 0
				' Beta is clamped to the range -1 to 1, so an entry of 1.7 becomes 1.0 and an
				' entry of -3 becomes -1.0.
				DblDendro(2).Beta = SpecialFunctions.ToDouble2(Action)
				If DblDendro(2).Beta < -1.0# Then DblDendro(2).Beta = -1.0#
				If DblDendro(2).Beta > 1.0# Then DblDendro(2).Beta = 1.0#
			End If

			DblDendro(2).Gamma = SpecialFunctions.ToDouble2(PanelObjPtr(23).V(0))

			He.Ptt.Title = StringTable.ReadString(700783) 'Default

			'Put the linkage types names into their proper place
			Dim Form(10) As String
			Dim Ncopy As Integer

			' Form has slots 0 to 10. An index above 10 raises an error, and the handler routes it
			' to DblEnd.
			Ncopy = SeriesModule.SplitByAnyChar(GlobalSettings.UpdateNotes(1596), StringTable.ReadString(78222), Form)
			DblDendro(2).LinkTypeName = Form(DblDendro(2).LinkType)
			DblDendro(1).LinkTypeName = Form(DblDendro(1).LinkType)

			Form = New String(10) {}
			Ncopy = SeriesModule.SplitByAnyChar(GlobalSettings.UpdateNotes(11), StringTable.ReadString(78222), Form)
			' DistanceType is zero-based here, so type 0 reads Form(1).
			DblDendro(2).DistanceTypeName = Form(DblDendro(2).DistanceType + 1)
			DblDendro(1).DistanceTypeName = Form(DblDendro(1).DistanceType + 1)

			Form = New String(10) {}
			Ncopy = SeriesModule.SplitByAnyChar(GlobalSettings.UpdateNotes(12), StringTable.ReadString(78222), Form)
			' ScaleType was fixed at 3 for record 2, so its name is always Form(4).
			DblDendro(2).ScaleTypeName = Form(DblDendro(2).ScaleType + 1)
			DblDendro(1).ScaleTypeName = Form(DblDendro(1).ScaleType + 1)
			Form = Nothing

			' Each stage runs for both records before the next stage starts, with a cancel poll
			' between stages.
			AxisScaling2.LoadTableData(DblDendro(1), Parms(0), PanelFrmPtr)
			AxisScaling2.LoadTableData(DblDendro(2), Parms(0), PanelFrmPtr)
			AxisScaling2.ComputeDistances(DblDendro(1), PanelFrmPtr)
			AxisScaling2.ComputeDistances(DblDendro(2), PanelFrmPtr)
			ChartHelpers.PollForCancel()
			AxisScaling2.ComputeClusterLinks(DblDendro(1), PanelFrmPtr)
			AxisScaling2.ComputeClusterLinks(DblDendro(2), PanelFrmPtr)
			ChartHelpers.PollForCancel()
			AxisScaling2.AssignClusters(DblDendro(1), PanelFrmPtr)
			AxisScaling2.AssignClusters(DblDendro(2), PanelFrmPtr)
			ChartHelpers.PollForCancel()

			' The display flags are read only from record 1.
			If DblDendro(1).ShowDendrogram = 1 Then
				DendroWmfCnt = DendroWmfCnt + 1
				' ReDim Preserve keeps earlier names and adds a slot at the new count.
				ReDim Preserve DblDendro(1).WmfName(DendroWmfCnt)
				DblDendro(1).WmfName(DendroWmfCnt) = PathHelper.CombinePath(StringTable.ReadString(971274), StringTable.ReadString(565155))

				DblDendroData.LoadFields(CStr(PanelObjPtr(45).V(0)))
				' Combines both scale types into one code. For example, LastIndex 2 and FirstIndex
				' 1 give 2 + 3 × 1 = 5. Codes outside 0 to 8 leave LabelL unset.
				DblDendroData.Parms.HeatmapDataType = Parms(0).LastIndex + 3 * Parms(0).FirstIndex
				DblDendroData.VarScaleType = Parms(0).LastIndex
				DblDendroData.RowScaleType = Parms(0).FirstIndex

				DblDendroIn.SPL.MetaFileName = DblDendro(1).WmfName(DendroWmfCnt)
				DblDendroIn.SPL.Labels.LabelT = StringTable.ReadString(700783)
				DblDendroIn.SPL.Labels.LabelX = StringTable.ReadString(145225)
				DblDendroIn.SPL.Labels.FooterLabel = StringTable.ReadString(833857)
				DblDendroIn.SPL.Labels.GroupLabel = StringTable.ReadString(153911)
				Select Case DblDendroData.Parms.HeatmapDataType
					Case 0
						DblDendroIn.SPL.Labels.LabelL = StringTable.ReadString(971293)
					Case 1
						DblDendroIn.SPL.Labels.LabelL = StringTable.ReadString(971314)
					Case 2
						DblDendroIn.SPL.Labels.LabelL = StringTable.ReadString(230634)
					Case 3
						DblDendroIn.SPL.Labels.LabelL = StringTable.ReadString(971314)
					Case 4
						DblDendroIn.SPL.Labels.LabelL = StringTable.ReadString(971329)
					Case 5
						DblDendroIn.SPL.Labels.LabelL = StringTable.ReadString(971408)
					Case 6
						DblDendroIn.SPL.Labels.LabelL = StringTable.ReadString(230634)
					Case 7
						DblDendroIn.SPL.Labels.LabelL = StringTable.ReadString(971493)
					Case 8
						DblDendroIn.SPL.Labels.LabelL = StringTable.ReadString(971578)
				End Select
				DblDendroIn.SPL.Labels.MinLabel = DblDendro(2).LinkTypeName
				DblDendroIn.SPL.Labels.MaxLabel = DblDendro(1).LinkTypeName
				' The middle label joins both linkage names, with the variable record's name
				' first.
				DblDendroIn.SPL.Labels.LabelM = StringTable.ReadString(971669) & DblDendroIn.SPL.Labels.MinLabel & StringTable.ReadString(971734) & DblDendroIn.SPL.Labels.MaxLabel

				DblDendroIn.SPL.EditInteractive = CInt(PanelObjPtr(46).V(0))
				If DblDendro(1).LabelVar > 0 Then
					DblDendroIn.SPL.Labels.LabelY = ProcDataHelpers.FormatValueLabel(DblDendro(1).VariableNames, 0.0#, 0, DblDendro(1).LabelVar)
				Else
					DblDendroIn.SPL.Labels.LabelY = StringTable.ReadString(145154)
				End If

				DblDendroIn.SPL.GraphicsInitType = 2

				Dim MyWorker As New BackgroundWorker
				' The editing form opens only when interactive editing is on and
				' GlobalSettings.IsSaved is false.
				If Not (DblDendroIn.SPL.EditInteractive = 0) And Not GlobalSettings.IsSaved Then
					Dim DblDendroFRM As ZENDEZO.DblDendroFrm = AppHost.Forms.GetDblDendroFrm()
					'Set some initializations
					DblDendroFRM.DendroInput.SPL = DblDendroIn.SPL.Clone
					DblDendroFRM.DendroInput.SPL.GraphicsInitType = 2
					DblDendroFRM.DendroInput.InString = CStr(PanelObjPtr(45).V(0))

					AppHost.Forms.GetDblDendroFrm().RowDendro = DblDendro(1).Clone
					AppHost.Forms.GetDblDendroFrm().VariableDendro = DblDendro(2).Clone

					AppHost.Forms.GetDblDendroFrm().VarScaleType = Parms(0).LastIndex
					AppHost.Forms.GetDblDendroFrm().RowScaleType = Parms(0).FirstIndex

					'This form takes on all the labeling
					AppHost.Forms.GetDblDendroFrm().ShowDialog()

					' The edited field string is saved back to panel entry 45 only when the form's
					' _isInitialized2 flag is false.
					If Not AppHost.Forms.GetDblDendroFrm()._isInitialized2 Then
						'Save the change
						PanelObjPtr(45).V(0) = DblDendroFRM.DendroInput.InString
					End If

					' Reloaded so that the heatmap is drawn from the possibly edited string.
					DblDendroData.LoadFields(CStr(PanelObjPtr(45).V(0)))

					AppHost.Forms.GetDblDendroFrm().Dispose()
				End If

				AxisScaling2.DrawHeatmap(DblDendroIn, DblDendroData, MyWorker, DblDendro(1), DblDendro(2))

				If DendroWmfCnt > 0 Then
					' The section list, title ruler and picture flags are set before SyncState
					' records the metafile names into the report state.
					AutoReportModule.WriteSectionList(20, 20, DblDendro(1).SectionCount, DblDendro(1).SectionList)
					He.TitleRuler = DblDendro(1).Ruler(1)
					He.PictureSizeFlag = 1
					He.FirstSectionTitle = 1
					AutoReportModule.SyncState(DendroWmfCnt, StringTable.ReadString(700783), 1, 1, 1, DblDendro(1).WmfName, DblDendro(1).SectionCount, PanelStatus, DblDendro(1).Ruler, DblDendro(1).SectionList, He)
				End If
			End If
			' Each table is written for the variable record (2) before the row record (1).
			If DblDendro(1).ShowClusters = 1 Then 'Show the clusters
				CorrelationAnalysis.WriteDendrogram(2, 0, New String(43) {}, DblDendro(2), He)
				CorrelationAnalysis.WriteDendrogram(2, 0, New String(43) {}, DblDendro(1), He)
			End If
			If DblDendro(1).ShowLinkages = 1 Then
				CorrelationAnalysis.WriteDendrogram(3, 0, New String(43) {}, DblDendro(2), He)
				CorrelationAnalysis.WriteDendrogram(3, 0, New String(43) {}, DblDendro(1), He)
			End If
			If DblDendro(1).ShowDistances = 1 Then
				CorrelationAnalysis.WriteDendrogram(4, 0, New String(43) {}, DblDendro(2), He)
				CorrelationAnalysis.WriteDendrogram(4, 0, New String(43) {}, DblDendro(1), He)
			End If
			ChartHelpers.PollForCancel()
			AxisScaling2.ReportClusters(DblDendro(1), He, PanelFrmPtr, PanelObjPtr)
			' A FormError from cluster reporting skips the section list and settings report.
			If Len(DblDendro(1).FormError) > 0 Then GoTo Dun

			ChartHelpers.PollForCancel()
			' SectionIndex is not assigned in this method, so it holds whatever value the field
			' already has.
			AutoReportModule.ReadSectionList(SectionIndex, DblDendro(1).SectionCount, DblDendro(1).SectionList, PanelStatus)
			PanelFrmPtr.BuildProcSettingsReport(1, He)
' On the normal path, the retry count and output view are reset before the cursor is restored.
Finish:
			GlobalSettings.UpdateRetryCount = 0
			AutoReportModule.RestoreOutputView(True)
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			Exit Sub
DblEnd:
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			SeriesModule.ShowErrorMessage()
			' Resume clears the error state and continues at Finish, so the cleanup there also
			' runs after an error.
			Resume Finish
Dun:
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			' Only the first non-empty FormError is shown, checked in record order 0, 1, 2.
			If Len(DblDendro(0).FormError) > 0 Then
				SeriesModule.ShowFatalMessage(DblDendro(0).FormError)
			ElseIf Len(DblDendro(1).FormError) > 0 Then
				SeriesModule.ShowFatalMessage(DblDendro(1).FormError)
			ElseIf Len(DblDendro(2).FormError) > 0 Then
				SeriesModule.ShowFatalMessage(DblDendro(2).FormError)
			End If

			GlobalSettings.UpdateRetryCount = 0
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		End Sub

	End Class
End Namespace
